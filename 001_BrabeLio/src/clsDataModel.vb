' Maps three database tables to LINQ to SQL entity classes. Each one reports edits to the
' DataContext change tracker through PropertyChanging and PropertyChanged events. Every column
' setter first checks whether the value really differs, then raises PropertyChanging, stores the
' field, and finally raises PropertyChanged with the property name, so the tracker can capture the
' old state before the mutation. tFoodGroupUser is the child side: its foreign keys pair with
' EntityRef references, and its association setters keep the key, the reference and the parent's
' collection in step. tVariation and tMetric are parent sides: their EntitySet collections call
' attach and detach callbacks that set the back reference on each child.
Option Strict Off
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


''' <summary>
''' Entity for dbo.tFoodGroupUser, a row that links one tUser to one tFoodGroup through nullable
''' keys, plus integer, decimal and bit columns stored per link.
''' </summary>
<Table(Name:="dbo.tFoodGroupUser")> _
Public Class tFoodGroupUser
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' A single shared argument object with an empty property name serves every
	''' SendPropertyChanging call. The empty name reports that the entity is about to change without
	''' naming the property, and sharing it avoids an allocation on each set.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Backing field for the identity primary key. Because of AutoSync.OnInsert, LINQ to SQL writes
	''' the database-generated value back here after an insert.
	''' </summary>
	Private _ID As Decimal
	
	''' <summary>
	''' Nothing means no food group is linked, which is a NULL in the column. The field is kept in
	''' step with _tFoodGroup by the tFoodGroup setter.
	''' </summary>
	Private _FoodGroupID As System.Nullable(Of Decimal)
	
	Private _UserID As System.Nullable(Of Decimal)
	
	Private _iOrder As Integer
	
	Private _iColumn As Integer
	
	Private _iColor As Decimal
	
	Private _IsExpandable As Boolean
	
	Private _IsParentButtonOnTop As Boolean
	
	Private _iCatalogStyle As Integer
	
	''' <summary>
	''' Deferred reference to the parent user. HasLoadedOrAssignedValue on this reference decides
	''' whether UserID may still be set directly.
	''' </summary>
	Private _tUser As EntityRef(Of tUser)
	
	Private _tFoodGroup As EntityRef(Of tFoodGroup)
	
	''' <summary>
	''' The references are created empty here so the association getters and setters never see
	''' Nothing. No parent is loaded until one is accessed or assigned.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._tUser = New EntityRef(Of tUser)()
		Me._tFoodGroup = New EntityRef(Of tFoodGroup)()
	End Sub
	
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			' An unchanged assignment raises no events, so the change tracker does not record a
			' modification for a no-op set.
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_FoodGroupID", DbType:="Decimal(18,0)")>  _
	Public Property FoodGroupID() As System.Nullable(Of Decimal)
		Get
			Return Me._FoodGroupID
		End Get
		Set
			' Nullable.Equals treats two empty values as equal and compares the values otherwise.
			' Setting Nothing over Nothing, or 5 over 5, does nothing.
			If (Me._FoodGroupID.Equals(value) = false) Then
				' Once the food group object has been loaded or assigned, changing the raw key
				' would make it disagree with that object, so the setter throws. Change the link
				' through the tFoodGroup property instead.
				If Me._tFoodGroup.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._FoodGroupID = value
				Me.SendPropertyChanged("FoodGroupID")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_UserID", DbType:="Decimal(18,0)")>  _
	Public Property UserID() As System.Nullable(Of Decimal)
		Get
			Return Me._UserID
		End Get
		Set
			If (Me._UserID.Equals(value) = false) Then
				' Same guard as FoodGroupID: after tUser is loaded or assigned, set the user
				' through the tUser property, not through this key.
				If Me._tUser.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._UserID = value
				Me.SendPropertyChanged("UserID")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_iOrder", DbType:="Int NOT NULL")>  _
	Public Property iOrder() As Integer
		Get
			Return Me._iOrder
		End Get
		Set
			If ((Me._iOrder = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iOrder = value
				Me.SendPropertyChanged("iOrder")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_iColumn", DbType:="Int NOT NULL")>  _
	Public Property iColumn() As Integer
		Get
			Return Me._iColumn
		End Get
		Set
			If ((Me._iColumn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iColumn = value
				Me.SendPropertyChanged("iColumn")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_iColor", DbType:="Decimal(18,0) NOT NULL")>  _
	Public Property iColor() As Decimal
		Get
			Return Me._iColor
		End Get
		Set
			If ((Me._iColor = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iColor = value
				Me.SendPropertyChanged("iColor")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_IsExpandable", DbType:="Bit NOT NULL")>  _
	Public Property IsExpandable() As Boolean
		Get
			Return Me._IsExpandable
		End Get
		Set
			If ((Me._IsExpandable = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsExpandable = value
				Me.SendPropertyChanged("IsExpandable")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_IsParentButtonOnTop", DbType:="Bit NOT NULL")>  _
	Public Property IsParentButtonOnTop() As Boolean
		Get
			Return Me._IsParentButtonOnTop
		End Get
		Set
			If ((Me._IsParentButtonOnTop = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsParentButtonOnTop = value
				Me.SendPropertyChanged("IsParentButtonOnTop")
			End If
			
		End Set
	End Property
	
	<Column(Storage:="_iCatalogStyle", DbType:="Int NOT NULL")>  _
	Public Property iCatalogStyle() As Integer
		Get
			Return Me._iCatalogStyle
		End Get
		Set
			If ((Me._iCatalogStyle = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iCatalogStyle = value
				Me.SendPropertyChanged("iCatalogStyle")
			End If
			
		End Set
	End Property
	
	''' <summary>
	''' Foreign key association: this row's UserID matches tUser.ID, and the parent lists this row
	''' in its tFoodGroupUsers collection.
	''' </summary>
	<Association(Name:="tUser_tFoodGroupUser", Storage:="_tUser", ThisKey:="UserID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tUser() As tUser
		Get
			Return Me._tUser.Entity
		End Get
		Set
			Dim previousValue As tUser = Me._tUser.Entity
			' The setter runs when the object differs or the reference has never been loaded or
			' assigned. The second case lets an explicit Nothing on an untouched reference still
			' mark it as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tUser.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The reference is cleared before this row is removed from the old parent's
				' collection. If that removal sets this property back to Nothing, the nested call
				' finds an assigned Nothing equal to its value and returns without doing anything.
				If (Not (previousValue) Is Nothing) Then
					Me._tUser.Entity = Nothing
					previousValue.tFoodGroupUsers.Remove(Me)
				End If
				Me._tUser.Entity = value
				If (Not (value) Is Nothing) Then
					' The row is added to the new parent's collection, and then the key is copied
					' straight into the field. For a user whose ID is 42, _UserID becomes 42
					' without going through the UserID setter, which would throw now that the
					' reference holds a value.
					value.tFoodGroupUsers.Add(Me)
					Me._UserID = value.ID
				Else
					' Clearing the user also empties the key, so the column is saved as NULL.
					Me._UserID = New System.Nullable(Of Decimal)()
				End If
				Me.SendPropertyChanged("tUser")
			End If
			
		End Set
	End Property
	
	''' <summary>
	''' Mirrors tUser for the food group side: FoodGroupID matches tFoodGroup.ID, and the parent's
	''' tFoodGroupUsers collection holds this row.
	''' </summary>
	<Association(Name:="tFoodGroup_tFoodGroupUser", Storage:="_tFoodGroup", ThisKey:="FoodGroupID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFoodGroup() As tFoodGroup
		Get
			Return Me._tFoodGroup.Entity
		End Get
		Set
			Dim previousValue As tFoodGroup = Me._tFoodGroup.Entity
			' As in tUser, an explicit Nothing on a reference that was never loaded is still
			' recorded as an assignment.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFoodGroup.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The old link is cleared first, then this row is removed from the previous
					' food group's collection, so a callback that sets this property to Nothing
					' meets an equal, assigned value.
					Me._tFoodGroup.Entity = Nothing
					previousValue.tFoodGroupUsers.Remove(Me)
				End If
				Me._tFoodGroup.Entity = value
				If (Not (value) Is Nothing) Then
					value.tFoodGroupUsers.Add(Me)
					' The new parent's ID is written to the field directly, bypassing the guarded
					' FoodGroupID setter.
					Me._FoodGroupID = value.ID
				Else
					Me._FoodGroupID = New System.Nullable(Of Decimal)()
				End If
				Me.SendPropertyChanged("tFoodGroup")
			End If
			
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raised before any field is written, with the shared empty-name arguments. Checking the
	''' backing event delegate skips the raise when nothing is subscribed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Raised after the field is written. Unlike the changing event, it allocates new arguments
	''' carrying the property name each time.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Entity for dbo.tVariation: a description, deleted and dirty bit flags, and three child
''' collections whose rows point back through VariationID.
''' </summary>
<Table(Name:="dbo.tVariation")>  _
Public Class tVariation
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _IsDeleted As Boolean
	
	Private _IsDirty As Boolean
	
	''' <summary>
	''' Children whose VariationID equals this ID. The set runs the attach and detach callbacks
	''' below as items are added or removed.
	''' </summary>
	Private _tFoodVariations As EntitySet(Of tFoodVariation)
	
	Private _tToppingVariations As EntitySet(Of tToppingVariation)
	
	Private _tVariationWebLangs As EntitySet(Of tVariationWebLang)
	
	Public Sub New()
		MyBase.New
		' Each collection gets its attach and detach callbacks at construction, so adding a child
		' to the set sets the child's tVariation to this object, and removing it clears that
		' reference.
		Me._tFoodVariations = New EntitySet(Of tFoodVariation)(AddressOf Me.attach_tFoodVariations, AddressOf Me.detach_tFoodVariations)
		Me._tToppingVariations = New EntitySet(Of tToppingVariation)(AddressOf Me.attach_tToppingVariations, AddressOf Me.detach_tToppingVariations)
		Me._tVariationWebLangs = New EntitySet(Of tVariationWebLang)(AddressOf Me.attach_tVariationWebLangs, AddressOf Me.detach_tVariationWebLangs)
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
	
	<Column(Storage:="_Descr", DbType:="NVarChar(200)")>  _
	Public Property Descr() As String
		Get
			Return Me._Descr
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side without throwing. Nothing
			' and an empty string count as different, so switching between them raises events.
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
	
	<Association(Name:="tVariation_tFoodVariation", Storage:="_tFoodVariations", ThisKey:="ID", OtherKey:="VariationID")>  _
	Public Property tFoodVariations() As EntitySet(Of tFoodVariation)
		Get
			Return Me._tFoodVariations
		End Get
		Set
			' Assign replaces the contents of the existing set rather than the set object, so the
			' callbacks wired in the constructor stay in force.
			Me._tFoodVariations.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tVariation_tToppingVariation", Storage:="_tToppingVariations", ThisKey:="ID", OtherKey:="VariationID")>  _
	Public Property tToppingVariations() As EntitySet(Of tToppingVariation)
		Get
			Return Me._tToppingVariations
		End Get
		Set
			Me._tToppingVariations.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tVariation_tVariationWebLang", Storage:="_tVariationWebLangs", ThisKey:="ID", OtherKey:="VariationID")>  _
	Public Property tVariationWebLangs() As EntitySet(Of tVariationWebLang)
		Get
			Return Me._tVariationWebLangs
		End Get
		Set
			Me._tVariationWebLangs.Assign(value)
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
	
	''' <summary>
	''' The parent announces a change, and the child's own tVariation setter is left to update the
	''' child's key and reference.
	''' </summary>
	Private Sub attach_tFoodVariations(ByVal entity As tFoodVariation)
		Me.SendPropertyChanging
		entity.tVariation = Me
	End Sub
	
	''' <summary>
	''' On removal from the set, the child's back reference is cleared, which goes through the
	''' child's tVariation setter.
	''' </summary>
	Private Sub detach_tFoodVariations(ByVal entity As tFoodVariation)
		Me.SendPropertyChanging
		entity.tVariation = Nothing
	End Sub
	
	''' <summary>
	''' Same attach pattern for topping variations: after announcing the change, the child's
	''' tVariation points to this parent.
	''' </summary>
	Private Sub attach_tToppingVariations(ByVal entity As tToppingVariation)
		Me.SendPropertyChanging
		entity.tVariation = Me
	End Sub
	
	Private Sub detach_tToppingVariations(ByVal entity As tToppingVariation)
		Me.SendPropertyChanging
		entity.tVariation = Nothing
	End Sub
	
	''' <summary>
	''' Same attach pattern for per-language rows: after announcing the change, the child's
	''' tVariation points to this parent.
	''' </summary>
	Private Sub attach_tVariationWebLangs(ByVal entity As tVariationWebLang)
		Me.SendPropertyChanging
		entity.tVariation = Me
	End Sub
	
	Private Sub detach_tVariationWebLangs(ByVal entity As tVariationWebLang)
		Me.SendPropertyChanging
		entity.tVariation = Nothing
	End Sub
End Class

''' <summary>
''' Entity for dbo.tMetric: a description, deleted and dirty flags, and five child collections whose
''' rows point back through MetricID.
''' </summary>
<Table(Name:="dbo.tMetric")>  _
Public Class tMetric
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Identity key that the child rows reference through their MetricID.
	''' </summary>
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _IsDeleted As Boolean
	
	Private _IsDirty As Boolean
	
	Private _tMaterialMetrics As EntitySet(Of tMaterialMetric)
	
	Private _tFoodLines As EntitySet(Of tFoodLine)
	
	Private _tToppings As EntitySet(Of tTopping)
	
	Private _tMetricWebLangs As EntitySet(Of tMetricWebLang)
	
	Private _tFoods As EntitySet(Of tFood)
	
	Public Sub New()
		MyBase.New
		' Each of the five sets is wired to a matching callback pair, so membership in a set and
		' each child's tMetric reference change together.
		Me._tMaterialMetrics = New EntitySet(Of tMaterialMetric)(AddressOf Me.attach_tMaterialMetrics, AddressOf Me.detach_tMaterialMetrics)
		Me._tFoodLines = New EntitySet(Of tFoodLine)(AddressOf Me.attach_tFoodLines, AddressOf Me.detach_tFoodLines)
		Me._tToppings = New EntitySet(Of tTopping)(AddressOf Me.attach_tToppings, AddressOf Me.detach_tToppings)
		Me._tMetricWebLangs = New EntitySet(Of tMetricWebLang)(AddressOf Me.attach_tMetricWebLangs, AddressOf Me.detach_tMetricWebLangs)
		Me._tFoods = New EntitySet(Of tFood)(AddressOf Me.attach_tFoods, AddressOf Me.detach_tFoods)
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
	
	<Column(Storage:="_Descr", DbType:="NVarChar(200)")>  _
	Public Property Descr() As String
		Get
			Return Me._Descr
		End Get
		Set
			' Null-tolerant comparison, the same as tVariation.Descr.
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
	
	<Association(Name:="tMetric_tMaterialMetric", Storage:="_tMaterialMetrics", ThisKey:="ID", OtherKey:="MetricID")>  _
	Public Property tMaterialMetrics() As EntitySet(Of tMaterialMetric)
		Get
			Return Me._tMaterialMetrics
		End Get
		Set
			' The existing set is kept and refilled with the given items, leaving its callbacks in
			' place.
			Me._tMaterialMetrics.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tMetric_tFoodLine", Storage:="_tFoodLines", ThisKey:="ID", OtherKey:="MetricID")>  _
	Public Property tFoodLines() As EntitySet(Of tFoodLine)
		Get
			Return Me._tFoodLines
		End Get
		Set
			Me._tFoodLines.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tMetric_tTopping", Storage:="_tToppings", ThisKey:="ID", OtherKey:="MetricID")>  _
	Public Property tToppings() As EntitySet(Of tTopping)
		Get
			Return Me._tToppings
		End Get
		Set
			Me._tToppings.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tMetric_tMetricWebLang", Storage:="_tMetricWebLangs", ThisKey:="ID", OtherKey:="MetricID")>  _
	Public Property tMetricWebLangs() As EntitySet(Of tMetricWebLang)
		Get
			Return Me._tMetricWebLangs
		End Get
		Set
			Me._tMetricWebLangs.Assign(value)
		End Set
	End Property
	
	<Association(Name:="tMetric_tFood", Storage:="_tFoods", ThisKey:="ID", OtherKey:="MetricID")>  _
	Public Property tFoods() As EntitySet(Of tFood)
		Get
			Return Me._tFoods
		End Get
		Set
			Me._tFoods.Assign(value)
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
	
	''' <summary>
	''' Adding a child to any of this entity's sets first raises PropertyChanging on the parent,
	''' then points the child's tMetric at this object.
	''' </summary>
	Private Sub attach_tMaterialMetrics(ByVal entity As tMaterialMetric)
		Me.SendPropertyChanging
		entity.tMetric = Me
	End Sub
	
	''' <summary>
	''' Removing a child clears its tMetric reference after announcing the change.
	''' </summary>
	Private Sub detach_tMaterialMetrics(ByVal entity As tMaterialMetric)
		Me.SendPropertyChanging
		entity.tMetric = Nothing
	End Sub
	
	Private Sub attach_tFoodLines(ByVal entity As tFoodLine)
		Me.SendPropertyChanging
		entity.tMetric = Me
	End Sub
	
	Private Sub detach_tFoodLines(ByVal entity As tFoodLine)
		Me.SendPropertyChanging
		entity.tMetric = Nothing
	End Sub
	
	Private Sub attach_tToppings(ByVal entity As tTopping)
		Me.SendPropertyChanging
		entity.tMetric = Me
	End Sub
	
	Private Sub detach_tToppings(ByVal entity As tTopping)
		Me.SendPropertyChanging
		entity.tMetric = Nothing
	End Sub
	
	Private Sub attach_tMetricWebLangs(ByVal entity As tMetricWebLang)
		Me.SendPropertyChanging
		entity.tMetric = Me
	End Sub
	
	Private Sub detach_tMetricWebLangs(ByVal entity As tMetricWebLang)
		Me.SendPropertyChanging
		entity.tMetric = Nothing
	End Sub
	
	''' <summary>
	''' Food rows attach the same way as the other four child types.
	''' </summary>
	Private Sub attach_tFoods(ByVal entity As tFood)
		Me.SendPropertyChanging
		entity.tMetric = Me
	End Sub
	
	''' <summary>
	''' A removed food row loses its link to this metric through its own tMetric setter.
	''' </summary>
	Private Sub detach_tFoods(ByVal entity As tFood)
		Me.SendPropertyChanging
		entity.tMetric = Nothing
	End Sub
End Class
